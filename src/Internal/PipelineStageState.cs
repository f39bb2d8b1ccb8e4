/*
 * Groups a state, a descriptor and a handle together.
 */
using System.Security;
internal struct PipelineStageState
{
    public su State;
    public aei Descriptor;
    public akp Handle;
}
