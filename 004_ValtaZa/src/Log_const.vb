' Holds one shared Log instance, which MailBoxItem uses to record entries, along with category
' name strings and a default Category value.
Imports torviRen

Module Log_const
    ' ValtaZa Log function
    Public MyGLog As New Log

    ' Category define
    Public Const LOG_DEBUG = "Debug"
    Public Const LOG_EXCEPTION = "Exception"
    Public Const LOG_GENERAL = "General"
    Public Const LOG_SECURITY = "Security"
    Public Const LOG_PERFORMANCE = "Performance"
    Public Const CategoryExtension As Category = Category.General
End Module
