/// <summary>The program's main database on this machine's SQL Server stand-in (scripts/services.sh).</summary>
internal static class Database
{
    public const string Connection = "Server=127.0.0.1,1433;Database=NewIndustry;User Id=sa;Password=brirobex";
}
