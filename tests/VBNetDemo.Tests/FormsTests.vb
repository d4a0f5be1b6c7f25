Imports VBNetDemo

Public Class FormsTests
    <Fact>
    Public Sub Demo1OpensWithItsColumnTypes()
        Using form As frmDemo1 = UI.Open(Of frmDemo1)()
            Dim grid As AxFlexCell.AxGrid = UI.Field(Of AxFlexCell.AxGrid)(form, "AxGrid1")
            Assert.Equal(7, grid.Cols)
            Assert.Equal("ComboBox", grid.Cell(0, 2).Text)
        End Using
    End Sub
End Class
