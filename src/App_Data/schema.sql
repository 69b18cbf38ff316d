-- The site's database: the discovery jobs' history, and the grid layouts that users store.
CREATE TABLE IF NOT EXISTS DiscoveryJobHistory (
    DiscoveryJobHistoryID INTEGER PRIMARY KEY AUTOINCREMENT,
    DiscoveryJobID INTEGER NOT NULL,
    ExecutedAt DATETIME NOT NULL,
    HostName TEXT,
    HostType TEXT,
    OperatingSystem TEXT,
    Tag TEXT,
    UserName TEXT,
    DependencyType TEXT,
    DependencyName TEXT,
    Results TEXT,
    SimulationMode BOOLEAN NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS GridSettings (
    GridName TEXT NOT NULL,
    ScreenResolution TEXT NOT NULL,
    PageSize INTEGER NOT NULL,
    PRIMARY KEY (GridName, ScreenResolution)
);
