' Stand-in for the maker's HardwareInitialize library: the machine's device registry, here one
' simulated device of each kind the arm uses, in the state of a healthy idle machine, and the
' one-axis debug dialog.
Imports IODriver
Imports MotionDriver

Namespace HardwareInitialize

    Public Class Hardware
        Public ReadOnly Property Axis As New AxisList
        Public ReadOnly Property Cyl As New CylinderList
        Public ReadOnly Property Sen As New SensorList
        Public ReadOnly Property Port As New PortList
        Public ReadOnly Property Cam As New CameraList

        ''' <summary>Ranges that hold the taught positions of stubs/PPparameter.vb; the Z axes are symmetric
        ''' around 0, since a height calibration may scan a Z axis towards -MaxPosition.</summary>
        Public Class AxisList
            Public ReadOnly Property PPX As New Motor("PPX", 0, 100000)
            Public ReadOnly Property PPY As New Motor("PPY", 0, 10000)
            Public ReadOnly Property PPZ1 As New Motor("PPZ1", -20000, 20000)
            Public ReadOnly Property PPZ2 As New Motor("PPZ2", -20000, 20000)
            Public ReadOnly Property NeedleZ As New Motor("NeedleZ", 0, 3000)
        End Class

        Public Class CylinderList
            Public ReadOnly Property DieTrashCan As New Cylinder("DieTrashCan")
            Public ReadOnly Property PepperPotVacuum As New Cylinder("PepperPotVacuum")
            Public ReadOnly Property BinIslandVacuum As New Cylinder("BinIslandVacuum")
            Public ReadOnly Property PP1Vacuum As New Cylinder("PP1Vacuum")
            Public ReadOnly Property PP2Vacuum As New Cylinder("PP2Vacuum")
            Public ReadOnly Property ADFlowLath0 As New Cylinder("ADFlowLath0")
            Public ReadOnly Property ADFlowLath1 As New Cylinder("ADFlowLath1")
            Public ReadOnly Property ADFlowCmpHL0 As New Cylinder("ADFlowCmpHL0")
            Public ReadOnly Property ADFlowCmpHL1 As New Cylinder("ADFlowCmpHL1")
        End Class

        Public Class SensorList
            Public ReadOnly Property PPZ1FlowSensor As New Sensor("PPZ1FlowSensor", e_ActNorMode.Normal)
            Public ReadOnly Property PPZ2FlowSensor As New Sensor("PPZ2FlowSensor", e_ActNorMode.Normal)
            Public ReadOnly Property PParmVacuumOK As New Sensor("PParmVacuumOK", e_ActNorMode.Active)
            Public ReadOnly Property PepperPotVacuumOK As New Sensor("PepperPotVacuumOK", e_ActNorMode.Active)
            Public ReadOnly Property PPXHomeSafe As New Sensor("PPXHomeSafe", e_ActNorMode.Active)
            Public ReadOnly Property EMSSTOP As New Sensor("EMSSTOP", e_ActNorMode.Open)
            Public ReadOnly Property PressureOK As New Sensor("PressureOK", e_ActNorMode.Active)
            Public ReadOnly Property DoorOpen1 As New Sensor("DoorOpen1", e_ActNorMode.Normal)
            Public ReadOnly Property DoorOpen2 As New Sensor("DoorOpen2", e_ActNorMode.Normal)
            Public ReadOnly Property DoorOpen3 As New Sensor("DoorOpen3", e_ActNorMode.Normal)
            Public ReadOnly Property DoorOpen4 As New Sensor("DoorOpen4", e_ActNorMode.Normal)
        End Class

        Public Class PortList
            Public ReadOnly Property LightControl As New LightControlPort
        End Class

        Public Class LightControlPort
            Public ReadOnly Property Rs232 As New Communication.ComRS232
        End Class

        Public Class CameraList
            Public ReadOnly Property WaferCCD As New SaulTechVision.CCD("WaferCCD")
            Public ReadOnly Property BinCCD As New SaulTechVision.CCD("BinCCD")
        End Class
    End Class

    ''' <summary>A plain dialog that shows one axis' name and positions.</summary>
    Public Class frmDebugMotion
        Inherits Form

        Private ReadOnly mInfo As New Label With {.Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericSansSerif, 12)}

        Public Sub New()
            Text = "Debug Motion"
            ClientSize = New Size(320, 120)
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(mInfo)
        End Sub

        Public Sub aaa_Initialize(Motor As Motor)
            Text = "Debug Motion " & Motor.AxisName
            mInfo.Text = String.Format("{0}{1}Command {2}{1}Feedback {3}", Motor.AxisName, vbCrLf, Motor.CommandPosition, Motor.FeedbackPosition)
        End Sub
    End Class

End Namespace
