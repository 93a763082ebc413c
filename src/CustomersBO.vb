Imports MicroFour.StrataFrame.Business

Public Class CustomersBO
    Inherits BusinessLayer

    Public Sub New()
        ' Ties this business object to the Customers table, both with and without a component
        ' container.
        MyBase.New("Customers")
    End Sub

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyBase.New("Customers", container)
    End Sub
End Class
