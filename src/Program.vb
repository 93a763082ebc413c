Imports MicroFour.StrataFrame.Business

Public Module Program
    Public Sub Main()
        ' Set before Form1 is created, because the business object reads from the database as soon
        ' as it is constructed.
        BusinessLayer.ConnectionString = My.Settings.ConnectionString
        Application.EnableVisualStyles()
        Application.Run(New Form1)
    End Sub
End Module
