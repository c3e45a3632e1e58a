Imports MotionDriver
Imports IODriver
Imports SaulTechVision

''' <summary>
''' Holds references to the machine's hardware only. Nothing here creates or opens a device.
''' </summary>
Public Class PParmHardware

    ''' <summary>
    ''' Each reference stays Nothing until assigned; RefreshStatus reads CommandPosition from PPZ1,
    ''' PPZ2 and Needle.
    ''' </summary>
    Public Property PPX As Motor
    Public Property PPZ1 As Motor
    Public Property PPZ2 As Motor
    Public Property Needle As Motor
    Public Property PPY As Motor

    ''' <summary>
    ''' RefreshStatus shows DieTrashCan only as On or Off, so any status other than GoOn shows as
    ''' Off.
    ''' </summary>
    Public Property DieTrashCan As Cylinder
    Public Property PP1Flow As Sensor
    Public Property PP2Flow As Sensor
    Public Property PParmVacuumOK As Sensor
    Public Property PepperPotVacuumOK As Sensor
    Public Property PPXHomeSafe As Sensor

    Public Property PP1Vacuum As Cylinder
    Public Property PP2Vacuum As Cylinder
    Public Property PepperPotVacuum As Cylinder
    Public Property BinIslandVacuum As Cylinder

    ''' <summary>
    ''' Both cameras draw into one display, so the alignment panel ends both live views before
    ''' starting either.
    ''' </summary>
    Public Property WaferCCD As CCD
    Public Property BinCCD As CCD

    Public Property EMSSTOP As Sensor
    Public Property PressureOK As Sensor
    Public Property Door1 As Sensor
    Public Property Door2 As Sensor
    Public Property Door3 As Sensor
    Public Property Door4 As Sensor
End Class
