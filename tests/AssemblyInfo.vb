' Forms drawn from several test classes at once crash Mono's drawing: the tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
' An exception in a form's event handler fails the test that threw it (see UIExceptions).
<Assembly: UIExceptions>
