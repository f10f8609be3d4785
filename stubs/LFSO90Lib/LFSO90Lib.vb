' Stand-in for the repository server's client library, LFSO90Lib. A repository is one plain text
' file: a "Name|Type" line names a template field, and each "- entry" line after a List field is
' one of its entries, in order. Update writes the file back.
Imports System.IO

Namespace LFSO90Lib

    Public Interface ILFDatabase
        ReadOnly Property TemplateFields As List(Of LFTemplateField)
        Function GetTemplateFieldByName(ByVal name As String) As LFTemplateField
    End Interface

    Public Class LFDatabase
        Implements ILFDatabase

        Private ReadOnly repositoryFile As String

        Public ReadOnly Property TemplateFields As New List(Of LFTemplateField) Implements ILFDatabase.TemplateFields

        Public Sub New(ByVal repositoryFile As String)
            Me.repositoryFile = repositoryFile
            For Each line As String In File.ReadAllLines(repositoryFile)
                If line.StartsWith("- ") Then
                    TemplateFields(TemplateFields.Count - 1).Entries.Add(line.Substring(2))
                ElseIf line.Contains("|") Then
                    Dim parts As String() = line.Split("|"c)
                    TemplateFields.Add(New LFTemplateField(Me, parts(0).Trim(), parts(1).Trim()))
                End If
            Next
        End Sub

        Public Function GetTemplateFieldByName(ByVal name As String) As LFTemplateField Implements ILFDatabase.GetTemplateFieldByName
            Dim field As LFTemplateField = TemplateFields.Find(Function(f) f.Name = name)
            If field Is Nothing Then Throw New ArgumentException("The repository has no template field named """ & name & """.")
            Return field
        End Function

        Friend Sub Save()
            Dim lines As New List(Of String)
            For Each field As LFTemplateField In TemplateFields
                lines.Add(field.Name & "|" & field.FieldType)
                For Each entry As String In field.Entries
                    lines.Add("- " & entry)
                Next
            Next
            File.WriteAllLines(repositoryFile, lines)
        End Sub
    End Class

    ''' <summary>
    ''' A template field; a List field's entries are numbered from 1 to Count.
    ''' </summary>
    Public Class LFTemplateField
        Private ReadOnly database As LFDatabase
        Friend ReadOnly Entries As New List(Of String)

        Public ReadOnly Property Name As String
        Public ReadOnly Property FieldType As String

        Friend Sub New(ByVal database As LFDatabase, ByVal name As String, ByVal fieldType As String)
            Me.database = database
            Me.Name = name
            Me.FieldType = fieldType
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Entries.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As String
            Get
                Return Entries(index - 1)
            End Get
        End Property

        Public Sub ClearDropDownList()
            Entries.Clear()
        End Sub

        Public Sub RemoveDropDownListEntry(ByVal index As Integer)
            Entries.RemoveAt(index - 1)
        End Sub

        ''' <summary>
        ''' Writes the repository file back with this field's entries as they stand.
        ''' </summary>
        Public Sub Update()
            database.Save()
        End Sub
    End Class
End Namespace
