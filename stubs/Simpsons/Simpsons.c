/* A plain stand-in for the game (Simpsons.exe), which can't be had here. It holds the memory layout
 * that stubs/DalnoZo/Game.vb reads, at the same fixed addresses: the game flow with its context, the
 * character manager with the player character, a car the player can be in and the game mode's car,
 * each car pointing at its own template whose eight shadow values sit at template + 0x12C.
 * Start it as "Simpsons menu" (at the menus), "Simpsons car" (in play, the player in the car) or
 * "Simpsons foot" (in play, the player on foot). It prints the eight values of each template at
 * the start and whenever they change, until it is ended. */
#define _GNU_SOURCE
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <sys/mman.h>
#include <unistd.h>

/* The same places as the constants in Game.vb. */
#define GAME_FLOW_ADDRESS 0x6C9014
#define GAME_FLOW_CONTEXT_OFFSET 0xC
#define GAMEPLAY_CONTEXT 5
#define MENU_CONTEXT 1
#define CHARACTER_MANAGER_ADDRESS 0x6C8584
#define CHARACTER_MANAGER_PLAYER_OFFSET 0x190
#define CHARACTER_CAR_OFFSET 0x15C
#define GAMEPLAY_MANAGER_ADDRESS 0x6C87F0
#define GAME_MODE_CAR_OFFSET 0x1A0
#define CAR_TEMPLATE_OFFSET 0xB4
#define TEMPLATE_SHADOW_OFFSET 0x12C

#define GLOBALS 0x6C8000u
#define OBJECTS 0x10000000u
#define GAME_FLOW (OBJECTS + 0x0000)
#define CHARACTER_MANAGER (OBJECTS + 0x1000)
#define PLAYER (OBJECTS + 0x2000)
#define GAMEPLAY_MANAGER (OBJECTS + 0x3000)
#define PLAYER_CAR (OBJECTS + 0x4000)
#define GAME_MODE_CAR (OBJECTS + 0x5000)
#define PLAYER_CAR_TEMPLATE (OBJECTS + 0x6000)
#define GAME_MODE_CAR_TEMPLATE (OBJECTS + 0x7000)

static void put(uint32_t address, uint32_t value)
{
    *(volatile uint32_t *)(uintptr_t)address = value;
}

static int map(uint32_t address, size_t size)
{
    return mmap((void *)(uintptr_t)address, size, PROT_READ | PROT_WRITE,
                MAP_PRIVATE | MAP_ANONYMOUS | MAP_FIXED_NOREPLACE, -1, 0) == (void *)(uintptr_t)address;
}

static void print_template(const char *name, uint32_t template, float last[8])
{
    float *values = (float *)(uintptr_t)(template + TEMPLATE_SHADOW_OFFSET);
    if (memcmp(values, last, sizeof(float) * 8) == 0)
        return;
    memcpy(last, values, sizeof(float) * 8);
    printf("%s:", name);
    for (int i = 0; i < 8; i++)
        printf(" %g", values[i]);
    printf("\n");
    fflush(stdout);
}

int main(int argc, char **argv)
{
    const char *state = argc > 1 ? argv[1] : "car";
    if (strcmp(state, "menu") && strcmp(state, "car") && strcmp(state, "foot")) {
        fprintf(stderr, "usage: Simpsons [menu|car|foot]\n");
        return 2;
    }
    if (!map(GLOBALS, 0x2000) || !map(OBJECTS, 0x8000)) {
        perror("mmap");
        return 1;
    }

    put(GAME_FLOW_ADDRESS, GAME_FLOW);
    put(GAME_FLOW + GAME_FLOW_CONTEXT_OFFSET, strcmp(state, "menu") ? GAMEPLAY_CONTEXT : MENU_CONTEXT);
    put(CHARACTER_MANAGER_ADDRESS, CHARACTER_MANAGER);
    put(CHARACTER_MANAGER + CHARACTER_MANAGER_PLAYER_OFFSET, PLAYER);
    put(PLAYER + CHARACTER_CAR_OFFSET, strcmp(state, "car") ? 0 : PLAYER_CAR);
    put(GAMEPLAY_MANAGER_ADDRESS, GAMEPLAY_MANAGER);
    put(GAMEPLAY_MANAGER + GAME_MODE_CAR_OFFSET, GAME_MODE_CAR);
    put(PLAYER_CAR + CAR_TEMPLATE_OFFSET, PLAYER_CAR_TEMPLATE);
    put(GAME_MODE_CAR + CAR_TEMPLATE_OFFSET, GAME_MODE_CAR_TEMPLATE);

    float player_car_last[8], game_mode_car_last[8];
    memset(player_car_last, 0xFF, sizeof player_car_last);
    memset(game_mode_car_last, 0xFF, sizeof game_mode_car_last);
    for (;;) {
        print_template("player car", PLAYER_CAR_TEMPLATE, player_car_last);
        print_template("game mode car", GAME_MODE_CAR_TEMPLATE, game_mode_car_last);
        usleep(50000);
    }
}
