/// <summary>
/// A row of thirteen values by position, V1 to V13, as ReservationRepository's arrival, stay and
/// departure lists return them.
/// </summary>
public class ev<T1, T2, T3, T4, T5, T6, T7, T8, T9, T10, T11, T12, T13>
{
    public T1 V1 { get; set; }
    public T2 V2 { get; set; }
    public T3 V3 { get; set; }
    public T4 V4 { get; set; }
    public T5 V5 { get; set; }
    public T6 V6 { get; set; }
    public T7 V7 { get; set; }
    public T8 V8 { get; set; }
    public T9 V9 { get; set; }
    public T10 V10 { get; set; }
    public T11 V11 { get; set; }
    public T12 V12 { get; set; }
    public T13 V13 { get; set; }
}
