' Example plugin (VBScript): adds itself to the Plugins menu; when run it adds 1 to the
' first Fuel Map cell (address &H10) of the open data file.

Function Identify_Plugin()
    Call File.addPlugin("Example Plugin", "Examples")
    Identify_Plugin = 1
End Function

Function Run_Plugin(folder)
    Dim v
    v = File.ReadByte(&H10) + 1
    Call File.WriteByte(&H10, v)
    Call File.Reload_Table("")
    Call File.displayNotification("Example Plugin: Fuel Map cell 1 is now " & v, 1500, "Blue")
    Run_Plugin = 1
End Function
