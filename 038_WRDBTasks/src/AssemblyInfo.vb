' The tests (tests/WRDB.Tests/TasksTests.vb) reach the program's Friend members.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("WRDB.Tests")>
