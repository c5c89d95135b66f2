Imports FamilyTreeTools

''' <summary>Builds the sample tree of the tests through the person, family and relation panels.</summary>
Public Module TreeHelper
    ''' <summary>Selects the combo item of a person ID ("ID：name").</summary>
    Public Sub Pick(cmb As ComboBox, id As Integer)
        cmb.SelectedIndex = cmb.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString().StartsWith(id & "："))
    End Sub

    Public Sub AddPerson(f As FamilyTree, first As String, x As Integer, y As Integer)
        f.toolNewPerson.PerformClick()
        Application.DoEvents()
        f.txtLastName.Text = "山田"
        f.txtFirstName.Text = first
        Dim p = Field(Of clsPerson)(f, "xNowPerson")
        p.X = x : p.Y = y
    End Sub

    ''' <summary>
    ''' A couple (0, 1) and two children (2, 3), a family of all four and a relation to 0 with an arrow.
    ''' </summary>
    Public Function BuildTree() As FamilyTree
        Dim f = NewTree()
        AddPerson(f, "太郎", 40, 40)
        AddPerson(f, "花子", 300, 40)
        Pick(f.cmbSpouse, 0)
        AddPerson(f, "一郎", 40, 300)
        Pick(f.cmbDad, 0) : Pick(f.cmbMam, 1)
        AddPerson(f, "次郎", 300, 300)
        Pick(f.cmbDad, 0) : Pick(f.cmbMam, 1)
        f.toolNewFamily.PerformClick()
        f.txtFamilyName.Text = "山田家"
        f.txtFamilyIDs.Text = "0,1,2,3"
        f.toolNewRelation.PerformClick()
        f.txtRelationName.Text = "本家"
        f.txtRelationIDs.Text = "0"
        f.txtArrowIDs1.Text = "0"
        Application.DoEvents()
        Return f
    End Function
End Module
