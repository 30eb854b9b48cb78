/// <summary>
/// The static constructor sets Instance to a new host, and each host creates its own Repository in
/// Store.
/// </summary>
public sealed class ServiceHost
{
    public ServiceHost()
    {
    }
    public static ServiceHost Instance;

    static ServiceHost()
    {
        Instance = new ServiceHost();
    }

    public Repository Store = new Repository();
}
