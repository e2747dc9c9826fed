' The wage balance table (MIBETRO.GZYE) opens the stock balance table's condition dialog ZZTJ and reads its fields.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("MIBETRO")>
