''' <summary>
''' Lists the value kinds a field can hold; typeBit means 0 or 1.
''' </summary>
Friend Enum TypeOfField
    typeChar
    typeString
    typeIntegerOrLong
    typeSingleOrDouble
    typeDateTime
    typeBoolean
    typeBit   '0,1
    typeString2Date
End Enum
