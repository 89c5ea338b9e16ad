''' <summary>
''' Holds the main form and passes status-bar text, output text and a cancel flag between the rest
''' of the program and that form. The AddOutputText and AddBoldOutputText overloads all pass black
''' and non-bold defaults into the four-argument AddOutputText, which appends to txtOut with its own
''' colour and weight.
''' </summary>
Friend Class AppMain

    Public MainForm As frmMain

    Private ReadOnly mAppl As Application
    Private mCancel As Boolean = False

    Public Sub New(ByVal pAppl As Application)
        mAppl = pAppl
        ' The form receives this instance so it can call back into it.
        MainForm = New frmMain(mAppl, Me)
    End Sub
    Friend Sub ShowMain()
        MainForm.ShowDialog()
    End Sub
    Public Sub UpdateStatusBar(ByVal pText As String)
        MainForm.ToolStripStatusLabel1.Text = pText
    End Sub
    Public Sub AddOutputText(ByVal pText As String)
        AddOutputText(pText, False, Color.Black)
    End Sub
    Public Sub AddOutputText(ByVal pText As String, ByVal pNoNewLine As Boolean)
        AddOutputText(pText, pNoNewLine, Color.Black)
    End Sub
    Public Sub AddOutputText(ByVal pText As String, ByVal pNoNewLine As Boolean, ByVal pColor As Color)
        AddOutputText(pText, pNoNewLine, pColor, False)
    End Sub
    Public Sub AddBoldOutputText(ByVal pText As String)
        AddOutputText(pText, False, Color.Black, True)
    End Sub
    Public Sub AddOutputText(ByVal pText As String, ByVal pNoNewLine As Boolean, ByVal pColor As Color, ByVal pBold As Boolean)
        With MainForm.txtOut
            ' A zero-length selection at the end of the text makes the SelectedText assignment
            ' append, and the selection font and colour apply only to the inserted text.
            .SelectionStart = Len(.Text)
            .SelectionLength = 0
            .SelectionFont = If(pBold, New Font(.Font, FontStyle.Bold), .Font)
            If IsNothing(pColor) Then
                .SelectionColor = Color.Black
            Else
                .SelectionColor = pColor
            End If
            If pNoNewLine Then
                .SelectedText = pText
            Else
                .SelectedText = pText & vbCrLf
            End If
        End With
    End Sub
    ''' <summary>
    ''' BuildFileList reads this before each file and stops, returning False, once it is True.
    ''' </summary>
    Public Property Cancel As Boolean
        Get
            Return mCancel
        End Get
        Set(ByVal value As Boolean)
            mCancel = value
        End Set
    End Property

End Class
