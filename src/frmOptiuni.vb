' Declares the controls of the Windows Forms form frmOptiuni as Friend WithEvents fields, so any
' code in the same assembly can reach them. Because the class is Partial, these fields join any
' other Partial declarations of frmOptiuni into one class. WithEvents lets a method with a Handles
' clause naming one of these fields attach to whichever control the field currently holds. Each
' field is Nothing until a control is assigned to it. Assigning a new control moves the
' Handles-bound handlers from the old instance to the new one.
Partial Public Class frmOptiuni
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Most of these fields come as a Button, PictureBox and Label triple with matching number
    ''' steps, for example Button30, PictureBox22 and Label35. Renaming one member of a triple also
    ''' breaks any Handles clause that names it.
    ''' </summary>
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents PictureBox27 As System.Windows.Forms.PictureBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents PictureBox28 As System.Windows.Forms.PictureBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents PictureBox29 As System.Windows.Forms.PictureBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents PictureBox30 As System.Windows.Forms.PictureBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents PictureBox31 As System.Windows.Forms.PictureBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' Button40 has no PictureBox or Label of its own, and Button41 carries on the triple pattern
    ''' with PictureBox32 and Label45.
    ''' </summary>
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents PictureBox32 As System.Windows.Forms.PictureBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    ''' <summary>
    ''' The numbering jumps here, from Button41 to Button62 and from PictureBox32 to PictureBox48.
    ''' Declaration order sets neither parenting nor tab order, so these gaps have no effect at run
    ''' time.
    ''' </summary>
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents PictureBox48 As System.Windows.Forms.PictureBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    ''' <summary>
    ''' From here on the fields are group boxes and input controls rather than button triples. Which
    ''' container each control sits in depends on which Controls collection it is added to, not on
    ''' where it is declared.
    ''' </summary>
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' ComboBox1 is the only combo box declared on this form.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    ''' <summary>
    ''' In the GroupBox19 fields, each TextBox is declared right after the Label with the next
    ''' number down, for example Label73 and TextBox20. Label69 comes after TextBox16.
    ''' </summary>
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    ''' <summary>
    ''' The label numbers fall from 76 to 74 here, while TextBox22 and TextBox21 sit between them.
    ''' </summary>
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    ''' <summary>
    ''' GroupBox20 is declared with one text box, TextBox28, and three labels.
    ''' </summary>
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox26 is the last field, and it follows Label82 in the same label and text box pattern
    ''' used for GroupBox21.
    ''' </summary>
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
End Class
