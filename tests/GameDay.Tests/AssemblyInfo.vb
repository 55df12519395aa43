' Mono's Windows Forms timers stop firing when test classes build forms on parallel threads,
' and the program's Settings and connection string are globals shared by every test.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
