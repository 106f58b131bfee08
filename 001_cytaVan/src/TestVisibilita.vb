' I moduli del programma sono Friend: i test (tests/tests.vbproj) chiamano le stesse routine che
' la finestra principale chiama dopo la scelta del file (cmDialog_Save / cmDialog_Load).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("tests")>
