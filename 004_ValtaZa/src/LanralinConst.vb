''' <summary>
''' What the proxy settings file their log entries under: the product and the categories of their
''' traces and errors.
''' </summary>
Public Class LanralinConst
    Public Const GProductId As TorviRen.Assembly = TorviRen.Assembly.ValtaZa
    Public Const trace As TorviRen.Category = TorviRen.Category.Trace
    Public Const ConstError As TorviRen.Category = TorviRen.Category.cError
End Class
