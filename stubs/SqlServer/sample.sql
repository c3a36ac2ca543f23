CREATE TABLE Ventes (Id INTEGER PRIMARY KEY, Produit TEXT NOT NULL, Quantite INTEGER NOT NULL, Montant REAL NOT NULL, Region TEXT);
INSERT INTO Ventes (Produit, Quantite, Montant, Region) VALUES ('Chaise', 4, 199.96, 'Québec');
INSERT INTO Ventes (Produit, Quantite, Montant, Region) VALUES ('Table', 1, 349.50, 'Montréal');
INSERT INTO Ventes (Produit, Quantite, Montant, Region) VALUES ('Lampe', 3, 89.85, NULL);
CREATE TABLE Clients (Id INTEGER PRIMARY KEY, Nom TEXT NOT NULL, Ville TEXT);
INSERT INTO Clients (Nom, Ville) VALUES ('Tremblay', 'Québec');
INSERT INTO Clients (Nom, Ville) VALUES ('Gagnon', 'Laval');
