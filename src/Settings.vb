''' <summary>
''' A named set of entries, each found by its section and key.
''' </summary>
Public Class Settings

    ''' <summary>
    ''' One setting's value.
    ''' </summary>
    Public Class Entry
        Public Value As String = ""
    End Class

    Public Name As String = ""
    Private m_Entries As New Dictionary(Of String, Entry)(StringComparer.OrdinalIgnoreCase)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The entry of a section and key; a missing one reads as empty and is kept once asked for.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal SectionName As String, ByVal KeyName As String) As Entry
        Get
            Dim Key As String = SectionName & vbNullChar & KeyName
            If Not m_Entries.ContainsKey(Key) Then m_Entries.Add(Key, New Entry)
            Return m_Entries(Key)
        End Get
    End Property

    ''' <summary>
    ''' Copies the name and every entry of the source.
    ''' </summary>
    Public Sub Copy(ByVal Source As Settings)
        Name = Source.Name
        m_Entries.Clear()
        For Each Pair As KeyValuePair(Of String, Entry) In Source.m_Entries
            m_Entries.Add(Pair.Key, New Entry With {.Value = Pair.Value.Value})
        Next
    End Sub

End Class
