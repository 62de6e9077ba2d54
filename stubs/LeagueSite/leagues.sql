-- The stand-in for the league web site that can't be had: the leagues list behind GetLeagueNameSQL.asp and CheckAccess.asp.
-- Each league's site is http://www.leaguehost.example/sites/<Site>; its database league_<Site> is made from league.sql on first use.
CREATE TABLE Leagues (Title VARCHAR(100) NOT NULL PRIMARY KEY, AccessCode VARCHAR(50) NOT NULL UNIQUE, Site VARCHAR(50) NOT NULL UNIQUE);
INSERT INTO Leagues (Title, AccessCode, Site) VALUES ('Demo League', 'DEMO-2026', 'demoleague'), ('Twilight League', 'TWI-2026', 'twilight');
