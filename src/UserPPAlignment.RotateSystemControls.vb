' Declares the buttons and text boxes held by the nested RotateSystem class of this user control,
' plus a delegate type with the standard sender and EventArgs signature for a save-undo event.
Partial Public Class UserPPAlignment
    Inherits System.Windows.Forms.UserControl

    Partial Private Class RotateSystem

        ''' <summary>
        ''' WithEvents lets methods of RotateSystem handle these controls' events through Handles
        ''' clauses, and assigning a new control to a field moves those handlers to it.
        ''' </summary>
        Public WithEvents btnPickHead As System.Windows.Forms.Button
        Public WithEvents btnPlaceHead As System.Windows.Forms.Button
        Public WithEvents btnPPXLeft As System.Windows.Forms.Button
        Public WithEvents btnPPXRight As System.Windows.Forms.Button
        Public WithEvents btnPP1TrashCan As System.Windows.Forms.Button
        Public WithEvents btnPP2TrashCan As System.Windows.Forms.Button
        Public WithEvents btnPP1ChangeCup As System.Windows.Forms.Button
        Public WithEvents btnPP2ChangeCup As System.Windows.Forms.Button

        Public WithEvents btnEndAcquire As System.Windows.Forms.Button
        Public WithEvents btnStartAcquire As System.Windows.Forms.Button

        Public WithEvents txtStartAcquire As System.Windows.Forms.TextBox
        Public WithEvents txtEndAcquire As System.Windows.Forms.TextBox

    End Class

    ' ##########################################################
    ' Save Undo Event
    Public Delegate Sub SaveUndoEventEventHandler(ByVal sender As Object, ByVal e As EventArgs)

End Class
