/// <summary>
/// Lists explicit values from 4 to 19 with 7 skipped, so a default zero value matches no member.
/// </summary>
internal enum TimingQuery
{
    VCache = 4,
    ResourceManager = 5,
    VertexStats = 6,
    Event = 8,
    Occlusion = 9,
    Timestamp = 10,
    TimestampDisjoint = 11,
    TimestampFreq = 12,
    PipelineTimings = 13,
    InterfaceTimings = 14,
    VertexTimings = 15,
    PixelTimings = 16,
    BandwidthTimings = 17,
    CacheUtilization = 18,
    MemoryPressure = 19
}
