' The programs keep their state in shared globals (Mod1) and open WinForms windows: tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
