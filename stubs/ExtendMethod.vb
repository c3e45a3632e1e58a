' Stand-in for the maker's ExtendMethod library: helpers that enable or disable a form's controls
' and attach change and key-press handlers to every input control inside a collection.
Imports System.Runtime.CompilerServices

Namespace ExtendMethod

    Public Module Methods

        ''' <summary>Disables every control of the collection but the named ones.</summary>
        <Extension()>
        Public Sub SetControlDisabled(Controls As Control.ControlCollection, ParamArray Without As String())
            For Each c As Control In Controls
                If Array.IndexOf(Without, c.Name) < 0 Then c.Enabled = False
            Next
        End Sub

        ''' <summary>Enables every control of the collection but the named ones.</summary>
        <Extension()>
        Public Sub SetControlEnabled(Controls As Control.ControlCollection, ParamArray Without As String())
            For Each c As Control In Controls
                If Array.IndexOf(Without, c.Name) < 0 Then c.Enabled = True
            Next
        End Sub

        Public Sub SetControlChangeEventsAdd(Controls As Control.ControlCollection, Handler As EventHandler)
            For Each c As Control In Controls
                If TypeOf c Is TextBoxBase OrElse TypeOf c Is NumericUpDown Then AddHandler c.TextChanged, Handler
                If TypeOf c Is NumericUpDown Then AddHandler DirectCast(c, NumericUpDown).ValueChanged, Handler
                If TypeOf c Is CheckBox Then AddHandler DirectCast(c, CheckBox).CheckedChanged, Handler
                If TypeOf c Is RadioButton Then AddHandler DirectCast(c, RadioButton).CheckedChanged, Handler
                If TypeOf c Is ComboBox Then AddHandler DirectCast(c, ComboBox).SelectedIndexChanged, Handler
                SetControlChangeEventsAdd(c.Controls, Handler)
            Next
        End Sub

        Public Sub SetControlChangeEventsRemove(Controls As Control.ControlCollection, Handler As EventHandler)
            For Each c As Control In Controls
                If TypeOf c Is TextBoxBase OrElse TypeOf c Is NumericUpDown Then RemoveHandler c.TextChanged, Handler
                If TypeOf c Is NumericUpDown Then RemoveHandler DirectCast(c, NumericUpDown).ValueChanged, Handler
                If TypeOf c Is CheckBox Then RemoveHandler DirectCast(c, CheckBox).CheckedChanged, Handler
                If TypeOf c Is RadioButton Then RemoveHandler DirectCast(c, RadioButton).CheckedChanged, Handler
                If TypeOf c Is ComboBox Then RemoveHandler DirectCast(c, ComboBox).SelectedIndexChanged, Handler
                SetControlChangeEventsRemove(c.Controls, Handler)
            Next
        End Sub

        Public Sub SetControlKeyPressEventsAdd(Controls As Control.ControlCollection, Handler As KeyPressEventHandler)
            For Each c As Control In Controls
                If TypeOf c Is TextBoxBase OrElse TypeOf c Is NumericUpDown Then AddHandler c.KeyPress, Handler
                SetControlKeyPressEventsAdd(c.Controls, Handler)
            Next
        End Sub

        Public Sub SetControlKeyPressEventsRemove(Controls As Control.ControlCollection, Handler As KeyPressEventHandler)
            For Each c As Control In Controls
                If TypeOf c Is TextBoxBase OrElse TypeOf c Is NumericUpDown Then RemoveHandler c.KeyPress, Handler
                SetControlKeyPressEventsRemove(c.Controls, Handler)
            Next
        End Sub

    End Module

End Namespace
