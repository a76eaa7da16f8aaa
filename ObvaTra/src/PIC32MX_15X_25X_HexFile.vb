Option Strict On

Public MustInherit Class PIC32MX_15X_25X_HexFile
  Inherits PIC32MX_1XX_2XX_HexFile

#Region " Chip-type-specific Constants "

  ''' <summary>
  ''' This is an exclusive end.
  ''' </summary>
  Public Overrides Function qui32Pic32PhysicalAddress_AfterBootFlash() As UInteger

    'PIC32_XX_15X_25X:  The end address for boot flash is different for every device type
    Return 532679680
  End Function

  ''' <summary>
  ''' This is an exclusive end. With the shared start it gives 131072 bytes of program flash, which
  ''' is 32768 canvas words.
  ''' </summary>
  Public Overrides Function qui32Pic32PhysicalAddress_AfterProgramFlash() As UInteger

    'PIC32_XX_15X_25X:  The end address for program flash is different for every device type
    Return 486670336
  End Function

#End Region

End Class
