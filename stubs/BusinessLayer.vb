' Stand-in for the business layer of the outside framework that the files import:
' a component that holds one table's rows, read and written through Npgsql.
Imports System.ComponentModel
Imports Npgsql

Namespace MicroFour.StrataFrame.Business
    Public Class BusinessLayer
        Inherits Component

        Public Shared Property ConnectionString As String
        ''' <summary>
        ''' ParentContainer and SynchronizingObject are only stored; nothing in this stub reads
        ''' them, whereas a component's SynchronizingObject conventionally marshals its events onto
        ''' the owning thread.
        ''' </summary>
        Public Property ParentContainer As ContainerControl
        Public Property SynchronizingObject As ISynchronizeInvoke
        Public ReadOnly Property CurrentDataTable As New DataTable
        Public ReadOnly Property Source As New BindingSource(CurrentDataTable, "")
        Private ReadOnly adapter As New NpgsqlDataAdapter
        Private ReadOnly table As String

        Protected Sub New(table As String)
            Me.table = table
            Dim builder As New NpgsqlCommandBuilder(adapter)
            Fill(New NpgsqlCommand, "FALSE")
            adapter.InsertCommand = builder.GetInsertCommand().Clone()
            adapter.InsertCommand.CommandText &= " RETURNING *"
        End Sub

        Protected Sub New(table As String, container As IContainer)
            Me.New(table)
            container.Add(Me)
        End Sub

        Public Sub Search(fields As String(), values As String())
            Dim cmd As New NpgsqlCommand, where = "TRUE"
            For i = 0 To fields.Length - 1
                If values(i) <> "" Then
                    where &= $" AND {fields(i)} ILIKE @p{i}"
                    cmd.Parameters.AddWithValue("p" & i, values(i) & "%")
                End If
            Next
            Fill(cmd, where)
        End Sub

        Private Sub Fill(cmd As NpgsqlCommand, where As String)
            cmd.CommandText = $"SELECT * FROM {table} WHERE {where}"
            cmd.Connection = New NpgsqlConnection(ConnectionString)
            adapter.SelectCommand = cmd
            CurrentDataTable.Clear()
            adapter.Fill(CurrentDataTable)
        End Sub

        Public Sub Add()
            Source.AddNew()
            Source.MoveLast() ' Mono's AddNew leaves the position where it was
        End Sub

        Public Sub Save()
            Source.EndEdit()
            adapter.Update(CurrentDataTable)
        End Sub

        Public Sub Undo()
            Source.CancelEdit()
            CurrentDataTable.RejectChanges()
            Source.ResetBindings(False)
        End Sub

        Public Sub DeleteCurrentRow()
            If Source.Current Is Nothing Then Return
            Dim row = CType(Source.Current, DataRowView).Row
            Source.RemoveCurrent()
            adapter.Update({row})
        End Sub
    End Class
End Namespace
