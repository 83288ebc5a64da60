''' <summary>
''' Carries a pass or fail flag and a message; ValidResult gives True with an empty message, and
''' NotValidResult gives False with the given message.
''' </summary>
Public Class ValidationResult
  Public Property IsValid As Boolean = true
  Public Property Message As String = ""
  
  Public Sub New(ByVal valid As Boolean, ByVal infoMsg As String)
    Me.IsValid = valid
    Me.Message = infoMsg
  End Sub
  
  Public Shared function ValidResult() as ValidationResult
    Return New ValidationResult(True, String.Empty)
  End Function
  
  Public Shared function NotValidResult(ByVal msg As String) as ValidationResult
    Return New ValidationResult(False, msg)    
  End Function
End Class

''' <summary>
''' The generic variant also carries a result object, which NotValidResult keeps even on failure.
''' </summary>
Public Class ValidationResult(Of T)
  Public Property IsValid As Boolean = true
  Public Property Message As String = ""
  Public Property ResultObject As T
  
  Public Sub New(ByVal valid As Boolean, ByVal infoMsg As String, ByVal result As T)
    Me.IsValid = valid
    Me.Message = infoMsg
    Me.ResultObject = result
  End Sub
  
  ''' <summary>
  ''' Sets only ResultObject, so IsValid stays True and Message stays empty from the property
  ''' initializers, which ValidResult relies on.
  ''' </summary>
  Public Sub New(ByVal result As T)
    Me.ResultObject = result
  End Sub
  
  Public Shared function ValidResult(ByVal result As T) as ValidationResult(Of T)
    Return New ValidationResult(Of T)(result)
  End Function
  
  Public Shared function NotValidResult(ByVal msg As String, ByVal result As T) as ValidationResult(Of T)
    Return New ValidationResult(Of T)(False, msg, result)
  End Function
End Class
