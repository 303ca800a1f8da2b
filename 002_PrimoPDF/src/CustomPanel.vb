''' <summary>
''' Contract for panels: one SetProps method returning a Boolean.
''' </summary>
Public Interface CustomPanel
    Function SetProps() As Boolean

End Interface
