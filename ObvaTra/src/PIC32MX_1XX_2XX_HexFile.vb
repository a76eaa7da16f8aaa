Option Strict On

Public MustInherit Class PIC32MX_1XX_2XX_HexFile
  Inherits PIC32HexFile

#Region " Chip-type-specific Constants "

  ''' <summary>
  ''' Row size follows from this, as 128 bytes.
  ''' </summary>
  Public Overrides Function qui32Pic32ProgramMemoryPageSizeInBytes() As UInteger

    'PIC32_1XX_2XX:  The program memory page size is always 1024 bytes
    Return 1024
  End Function

#End Region

End Class
