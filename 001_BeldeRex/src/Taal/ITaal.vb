Namespace Taal
''' <summary>
''' A window whose texts CLSTaal sets again after switching language (VanTaalNaam).
''' </summary>
Public Interface ITaal
    Sub ZetTaal()
End Interface
End Namespace
