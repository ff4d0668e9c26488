''' <summary>
''' Codes that frmGoodsReceivedSupplier reads through its Imports QuaveLin.SharedClass: the export
''' flag of a document, the value of a granted group permission and the document type code that
''' Transac.DocumentExist takes for a goods received document.
''' </summary>
Public Module SharedClass

    ''' <summary>
    ''' Export flag of Transac_Header, as DataModule.ShowExportStatus reads it (1 is exported).
    ''' </summary>
    Public Enum ExportStatus As Short
        NotExportYet = 0
    End Enum

    ''' <summary>
    ''' Created, Modified, Deleted, Approved of a GroupPermissionRecord hold 1 when granted.
    ''' </summary>
    Public Enum RecordPermission As Short
        Allow = 1
    End Enum

    ''' <summary>
    ''' Document type codes of Transac.DocumentExist: 11 is a goods received document ("A").
    ''' </summary>
    Public Enum RefType As Integer
        Received_Supplier = 11
    End Enum

End Module
