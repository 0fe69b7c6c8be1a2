' Stand-in for DevExpress (not served by any registry here): one assembly holding the parts the program uses,
' one folder per area (Editors, Grid, Bars, Reports), Windows Forms underneath.
