Option Strict Off
Option Explicit On
Module ErrHandler

    ''' <summary>
    ''' Tells the user which procedure failed and why, from the Err object that On Error left.
    ''' </summary>
    Public Sub ReportError(ByVal ProcName As String)
        MsgBox("Error in " & ProcName & ": " & Err.Description, MsgBoxStyle.Critical, "Program Error")
    End Sub
End Module
