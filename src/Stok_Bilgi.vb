''' <summary>
''' Carries one record's values in public, writable fields with no methods or checks; each field
''' starts at zero or an empty string until assigned.
''' </summary>
Public Class Stok_Bilgi

    Public Stok_Id As Int64 = 0
    Public Stok_kod As String = ""
    Public Stok_adi As String = ""
    Public Stok_afiy As Double = 0
    Public Stok_sfiy As Double = 0
    Public Stok_akdv As Double = 0
    Public Stok_skdv As Double = 0
    Public Stok_brm As String = ""
    Public Stok_barkod As String = ""
    Public Stok_isk As Double = 0
    Public Stok_kalan As Double = 0
    Public Stok_barmik As Double = 0

End Class
