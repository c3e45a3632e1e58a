''' <summary>
''' Defines arm status error codes and numbering for arm motors and vacuum channels; the error
''' values are distinct powers of two, so several can be OR-ed together.
''' </summary>
Public Enum e_PParmStsErrorCode
    NoError = 0
    HomeError = 1
    CylinderError = 2
    MotorError = 4
    PPArmDiePickError = 8
    PPArmDieBondError = 16
    PPArmGoSpaceError = 32
End Enum

''' <summary>
''' Numbering starts at 1, so a default zero value matches no named motor.
''' </summary>
Public Enum e_PPMotorID
    PPX = 1
    PPZ1 = 2
    PPZ2 = 3
    NeedleZ = 4
    PPY = 5
End Enum
''' <summary>
''' Also starts at 1, leaving zero unnamed.
''' </summary>
Public Enum e_PPArmVacuumID
    VacPPZ1 = 1
    VacPPZ2 = 2
    VacPepperPot = 3
    VacTrashCan = 4

End Enum
