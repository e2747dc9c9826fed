' 库存报表 (FKGNCX) asks for the name of the report it saves with FKMXBName and reads its fields.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("FKGNCX")>
