/*
 * Replaces the test executive engine's native C API (utacore.dll, pubapi.dll) for the project's
 * own code: a plain in-memory stand-in, built by gcc into bin/libUtaNative.so. Each assembly that
 * declares the imports maps them here with its <Assembly>.dll.config (dllmap + dllentry: the entry
 * `_Name@N` is the symbol `Name`). Only the entries the project's code calls have a body. The
 * UtaStandIn* calls are no part of the engine's API: they let a host (an example, a test) declare
 * what the engine would hold (symbols, selectors, modules, search-path layers, operator abort).
 */
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <stdio.h>

typedef struct Data {
	char *name, *type, *desc, *str;	/* type is the bare name: "Int32", "Real64", "String", ... */
	int i32;
	double r64;
} Data;

/* A symbol table and a parm block are one kind of object: a named list of named data. */
typedef struct Block {
	char *name;
	int n;
	Data **items;
} Block;

typedef struct Module {
	char *name;
	struct Module *master;
	Block parms;
	int nchan;
	struct Module **chans;
} Module;

typedef struct Layer {
	int type, n;
	char **dirs;
} Layer;

typedef struct Category {
	int type, n;
	Layer **layers;
} Category;

static int ntables, nselectors, ncategories, nreports, current = -1;
static Block **tables;
static char **selectors, **reports;
static Category **categories;
static volatile int operatorAbort;

#define APPEND(arr, n, v) ((arr) = realloc((arr), ((n) + 1) * sizeof *(arr)), (arr)[(n)++] = (v))

static int same(const char *a, const char *b, int matchCase)
{
	return a && b && (matchCase ? strcmp(a, b) : strcasecmp(a, b)) == 0;
}

static Data *blockFind(Block *b, const char *name, int matchCase)
{
	for (int i = 0; i < b->n; i++)
		if (same(b->items[i]->name, name, matchCase))
			return b->items[i];
	return NULL;
}

/* Adds a data object of the given type ("CUtaInt32" or "Int32") to a block; NULL if the name is taken. */
static Data *blockDeclare(Block *b, const char *name, const char *type, const char *desc)
{
	if (!name || !type || blockFind(b, name, 0))
		return NULL;
	Data *d = calloc(1, sizeof *d);
	d->name = strdup(name);
	d->type = strdup(strncmp(type, "CUta", 4) == 0 ? type + 4 : type);
	d->desc = strdup(desc ? desc : "");
	d->str = strdup("");
	APPEND(b->items, b->n, d);
	return d;
}

/* ---- symbol tables ---- */

Block *UtaTableRegFindTable(const char *name, int matchCase)
{
	for (int i = 0; i < ntables; i++)
		if (same(tables[i]->name, name, matchCase))
			return tables[i];
	return NULL;
}

Data *UtaTableRegFindData(const char *symbol, int symbolMatchCase, const char *table, int tableMatchCase)
{
	Block *t = UtaTableRegFindTable(table, tableMatchCase);
	return t ? blockFind(t, symbol, symbolMatchCase) : NULL;
}

Data *UtaStandInDeclareSymbol(const char *table, const char *name, const char *type)
{
	Block *t = UtaTableRegFindTable(table, 1);
	if (!t) {
		t = calloc(1, sizeof *t);
		t->name = strdup(table);
		APPEND(tables, ntables, t);
	}
	return blockDeclare(t, name, type, "");
}

/* ---- data values ---- */

const char *UtaDataGetTypeName(Data *d) { return d->type; }
int UtaInt32GetValue(Data *d) { return d->i32; }
void UtaInt32SetValue(Data *d, int value) { d->i32 = value; }
double UtaReal64GetValue(Data *d) { return d->r64; }
void UtaReal64SetValue(Data *d, double value) { d->r64 = value; }
const char *UtaStringGetValue(Data *d) { return d->str; }

void UtaStringSetValue(Data *d, const char *value)
{
	free(d->str);
	d->str = strdup(value ? value : "");
}

/* ---- sequence: operator abort ---- */

int UtaIsOperatorAbort(void) { return __atomic_load_n(&operatorAbort, __ATOMIC_SEQ_CST); }
int UtaKeepAlive(void) { return 1; }
void UtaStandInSetOperatorAbort(int abort) { __atomic_store_n(&operatorAbort, abort != 0, __ATOMIC_SEQ_CST); }

/* ---- report messages ---- */

void VSendReportMsg(const char *message) { APPEND(reports, nreports, strdup(message ? message : "")); }
int UtaStandInReportMsgCount(void) { return nreports; }
const char *UtaStandInReportMsgAt(int index) { return index >= 0 && index < nreports ? reports[index] : NULL; }

/* ---- selectors (variants) ---- */

const char *VGetSelector(void) { return current >= 0 ? selectors[current] : NULL; }
unsigned short VGetSelectorArraySize(void) { return (unsigned short)nselectors; }
const char *VGetSelectorAt(int index) { return index >= 0 && index < nselectors ? selectors[index] : NULL; }

int VSetSelector(const char *name)
{
	for (int i = 0; i < nselectors; i++)
		if (same(selectors[i], name, 1)) {
			current = i;
			return 1;
		}
	return 0;
}

void UtaStandInAddSelector(const char *name) { APPEND(selectors, nselectors, strdup(name)); }

/* ---- hardware modules, channels and their parms ---- */

static Module *newModule(const char *name, Module *master)
{
	Module *m = calloc(1, sizeof *m);
	m->name = strdup(name ? name : "");
	m->parms.name = m->name;
	m->master = master;
	return m;
}

Module *UtaStandInDeclareModule(const char *name) { return newModule(name, NULL); }

/* Channel ids count from 1. */
unsigned short UtaHwModDeclareChannel(Module *m, const char *name)
{
	APPEND(m->chans, m->nchan, newModule(name, m));
	return (unsigned short)m->nchan;
}

Module *UtaHwModGetChannel(Module *m, int id) { return id >= 1 && id <= m->nchan ? m->chans[id - 1] : NULL; }
Block *UtaHwModGetParmBlock(Module *m) { return &m->parms; }
int UtaHwModIsChannel(Module *m) { return m->master != NULL; }
Module *UtaHwModGetMasterModule(Module *m) { return m->master; }
const char *UtaHwModGetName(Module *m) { return m->name; }

Data *UtaHwModDeclareParm(Module *m, Block *pb, const char *name, const char *type, const char *desc)
{
	return blockDeclare(pb ? pb : &m->parms, name, type, desc);
}

/* ---- search-path categories and layers ---- */

Category *UtaFPathRegFindCategoryByType(int type)
{
	for (int i = 0; i < ncategories; i++)
		if (categories[i]->type == type)
			return categories[i];
	return NULL;
}

Layer *UtaFPathCategoryFindLayerByType(Category *c, int type)
{
	for (int i = 0; i < c->n; i++)
		if (c->layers[i]->type == type)
			return c->layers[i];
	return NULL;
}

Layer *UtaStandInDeclareLayer(int categoryType, int layerType)
{
	Category *c = UtaFPathRegFindCategoryByType(categoryType);
	if (!c) {
		c = calloc(1, sizeof *c);
		c->type = categoryType;
		APPEND(categories, ncategories, c);
	}
	Layer *l = UtaFPathCategoryFindLayerByType(c, layerType);
	if (!l) {
		l = calloc(1, sizeof *l);
		l->type = layerType;
		APPEND(c->layers, c->n, l);
	}
	return l;
}

int UtaFPathLayerGetSize(Layer *l) { return l->n; }

/* Directory ids count from 1. */
const char *UtaFPathLayerGetDir(Layer *l, int id) { return id >= 1 && id <= l->n ? l->dirs[id - 1] : NULL; }

void UtaFPathLayerAddDir(Layer *l, const char *dir) { APPEND(l->dirs, l->n, strdup(dir)); }

void UtaFPathLayerAddHeadDir(Layer *l, const char *dir)
{
	UtaFPathLayerAddDir(l, dir);
	char *head = l->dirs[l->n - 1];
	memmove(l->dirs + 1, l->dirs, (l->n - 1) * sizeof *l->dirs);
	l->dirs[0] = head;
}

/* Replaces each %NAME% by the environment variable NAME; an unknown name stays as written. */
const char *UtaFPathExpandPath(const char *path)
{
	static char *out;
	size_t len = 0;
	free(out);
	out = malloc(1);
	for (const char *p = path; p && *p; ) {
		const char *end = *p == '%' ? strchr(p + 1, '%') : NULL, *val = NULL, *from = p;
		size_t n = 1;
		if (end) {
			char name[256];
			snprintf(name, sizeof name, "%.*s", (int)(end - p - 1), p + 1);
			val = getenv(name);
		}
		if (val) {
			from = val;
			n = strlen(val);
			p = end + 1;
		} else
			p++;
		out = realloc(out, len + n + 1);
		memcpy(out + len, from, n);
		len += n;
	}
	out[len] = 0;
	return out;
}
