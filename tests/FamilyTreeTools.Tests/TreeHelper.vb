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
        Dim card = Field(Of ctrlPerson())(f, "objPerson")(Field(Of clsPerson)(f, "xNowPerson").ID)
        Drag(card.picMove, x - card.MyPerson.X, y - card.MyPerson.Y)
    End Sub

    ''' <summary>Gives person 0 a red photo at this path through the panel's file dialog.</summary>
    Public Sub GivePhoto(f As FamilyTree, file As String)
        Drag(Field(Of ctrlPerson())(f, "objPerson")(0).lblName, 0, 0)
        Answer(Sub() f.btnOpenFileDialog.PerformClick(), FileName(RedPicture(file)))
    End Sub

    ''' <summary>Sends a mouse event to a control, as the mouse would.</summary>
    Public Sub Mouse(c As Control, kind As String, x As Integer, y As Integer, Optional button As MouseButtons = MouseButtons.Left)
        c.GetType().GetMethod("On" & kind, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    ''' <summary>Presses the left button on a control, moves it by (dx, dy) and lets go.</summary>
    Public Sub Drag(c As Control, dx As Integer, dy As Integer)
        Mouse(c, "MouseDown", 5, 5)
        Mouse(c, "MouseMove", 5 + dx, 5 + dy)
        Mouse(c, "MouseUp", 5 + dx, 5 + dy)
        Application.DoEvents()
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
        Dim label = Field(Of Label())(f, "objRelation")(0)
        Drag(label, 460 - (label.Left - f.picMain.Left), 60 - (label.Top - f.picMain.Top))
        Application.DoEvents()
        Return f
    End Function
End Module
