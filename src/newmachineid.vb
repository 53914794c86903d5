''' <summary>
''' The machine master under the name the hidden menu group opens (tnmenu Button42): the same
''' screen as machineid, whose designer and resources it uses.
''' </summary>
Public Class newmachineid
    Inherits machineid
End Class
