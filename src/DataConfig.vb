''' <summary>
''' Everything the program knows of one module: its analog input, its own RS-485 settings and the
''' ambient temperature it measures.
''' </summary>
Public Class DataConfig
    Public Const Model As String = "RAI20"

    Friend m_Ai1 As New AnalogInput
    Public PortConfig As New PortConfig
    Public AmbTmp As Single = 0

    Public ReadOnly Property Ai() As AnalogInput
        Get
            Return m_Ai1
        End Get
    End Property
End Class
