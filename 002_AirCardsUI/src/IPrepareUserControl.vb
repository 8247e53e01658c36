''' <summary>
''' Implemented by control that may be loaded to PrepareTestForm
''' </summary>
''' <remarks></remarks>
Public Interface IPrepareUserControl
    ''' <summary>
    ''' Returns true if the control's state was accepted
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Validate() As Boolean
End Interface
