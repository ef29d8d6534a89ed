' Tests of both parts set the module globals (data folder, connection strings): one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
