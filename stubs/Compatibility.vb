' Stand-in for Microsoft.VisualBasic.Compatibility.VB6, the VB6 compatibility library, which is not
' to be had off Windows. Only what VELRENIA calls: FixedLengthString and DriveListBox.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' A string that always holds MaxChars characters: shorter values are padded with spaces,
    ''' longer ones are cut.
    ''' </summary>
    Public Class FixedLengthString
        Private m_MaxChars As Integer
        Private m_Value As String

        Public Sub New(ByVal MaxChars As Integer)
            m_MaxChars = MaxChars
            Value = ""
        End Sub

        Public Property Value() As String
            Get
                Return m_Value
            End Get
            Set(ByVal NewValue As String)
                m_Value = Left(NewValue & Space(m_MaxChars), m_MaxChars)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The VB6 drive list: a ComboBox that lists, when created, each mapped network drive as
    ''' "m: [\\server\share]". Off Windows there are no local drive letters to list.
    ''' </summary>
    Public Class DriveListBox
        Inherits System.Windows.Forms.ComboBox

        Public Sub New()
            For Each Drive As KeyValuePair(Of String, String) In Global.VELRENIA.WmiStandIn.MappedDrives()
                Items.Add(LCase(Drive.Key) & " [" & Drive.Value & "]")
            Next
        End Sub
    End Class
End Namespace
